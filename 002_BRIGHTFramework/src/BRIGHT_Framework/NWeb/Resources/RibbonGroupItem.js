/* RibbonGroupItem: an item takes bs-settings-background-color-on while the mouse is over it and
   bs-settings-background-color-off otherwise. */
function BSRibbonGroupItem(iItem) {
    iItem.style.cursor = 'pointer';
    iItem.addEventListener('mouseenter', function () { iItem.style.backgroundColor = iItem.getAttribute('bs-settings-background-color-on'); });
    iItem.addEventListener('mouseleave', function () { iItem.style.backgroundColor = iItem.getAttribute('bs-settings-background-color-off'); });
}
