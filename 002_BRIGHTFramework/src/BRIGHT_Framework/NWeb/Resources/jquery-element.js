/* jquery-element: an outside library, not shipped; the framework's plain scripts use the browser's DOM instead. */
