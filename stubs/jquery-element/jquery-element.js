/* Blank stand-in for jquery-element, a jQuery plugin that no package registry serves and that no script of the framework calls.
   The page's resource list (NPage.Page) asks for it as BRIGHT_Framework.jquery-element.js, so the framework embeds this file under that name. */
