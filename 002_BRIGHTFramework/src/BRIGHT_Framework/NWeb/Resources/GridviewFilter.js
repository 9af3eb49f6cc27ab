/* GridviewFilter: where the grid has its filter box (bs-id filter-field, shown while
   pFilterEnabledYN), typing in it (or Enter, or the magnifier) narrows the grid's rows. */
function BSGridviewFilter(iGrid, iElement) {
    var field = BSGlobal.mGetPart(iElement.id, 'filter-field'), icon = BSGlobal.mGetPart(iElement.id, 'filter-image');
    var input = field && (field.tagName === 'INPUT' ? field : field.querySelector('input[type=text], input:not([type])'));
    if (!input) return;
    var timer = null;
    function apply() { clearTimeout(timer); iGrid.mFilter(input.value); }
    input.addEventListener('input', function () { clearTimeout(timer); timer = setTimeout(apply, 300); });
    input.addEventListener('keydown', function (iEvent) { if (iEvent.key === 'Enter') { iEvent.preventDefault(); apply(); } });
    if (icon) icon.addEventListener('click', function (iEvent) { iEvent.preventDefault(); apply(); });
}
