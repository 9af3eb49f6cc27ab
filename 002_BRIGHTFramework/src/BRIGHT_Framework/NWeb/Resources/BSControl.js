/* BSControl: no client behaviour of its own in this plain form; the server-rendered control posts back as it is. */
