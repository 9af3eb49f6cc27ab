/* GridviewExport: the print button (bs-id export-print, whose own script only cancels the click)
   prints the page; CSV, XLS and PDF post back through Gridview.mExport. */
function BSGridviewExport(iElement) {
    var print = BSGlobal.mGetPart(iElement.id, 'export-print');
    if (print) print.addEventListener('click', function () { window.print(); });
}
