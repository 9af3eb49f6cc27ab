/* Blank stand-in for jquery-scroll, a jQuery scroll plugin with its own styles that no package registry serves (npm's jquery-scroll is
   another library, a scroll-to module for bundlers) and that no script of the framework calls. The page's resource list (NPage.Page)
   asks for it as BRIGHT_Framework.jquery-scroll.js, so the framework embeds this file under that name. */
