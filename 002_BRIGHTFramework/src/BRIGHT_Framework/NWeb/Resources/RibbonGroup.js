/* RibbonGroup: a click on the header's marker expands the group (all items, 80 pixels each) or
   collapses it to its first item; it starts as bs-settings-default-expanded says. */
function BSRibbonGroup(iGroup) {
    var header = iGroup.children[0], marker = header.children[1], items = Array.prototype.slice.call(iGroup.children[1].children);
    var expanded = iGroup.getAttribute('bs-settings-default-expanded') === 'true';
    function show() {
        items.forEach(function (iItem, iIndex) { iItem.style.display = expanded || iIndex === 0 ? 'inline-block' : 'none'; });
        iGroup.style.width = (expanded ? items.length : 1) * 80 + 'px';
        if (items.length > 1) marker.innerHTML = expanded ? '&#171;' : '&#187;';
    }
    if (items.length > 1) {
        marker.style.cursor = 'pointer';
        marker.addEventListener('click', function () { expanded = !expanded; show(); });
    }
    items.forEach(BSRibbonGroupItem);
    show();
}
