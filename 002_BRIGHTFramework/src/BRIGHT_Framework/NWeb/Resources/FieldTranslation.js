/* FieldTranslation: only the default language's row shows; the arrow (navigation-cell) shows or
   hides the other languages' rows (sFieldTranslationItemOff). Every box posts back as typed. */
BSGlobal.mRegister('FieldTranslation', function (iElement) {
    BSField.call(this, iElement);
    var table = BSGlobal.mGetPart(iElement.id, 'table'), cell = BSGlobal.mGetPart(iElement.id, 'navigation-cell'), open = false;
    function show() {
        Array.prototype.forEach.call(table.rows, function (iRow) {
            if (iRow.className === 'sFieldTranslationItemOff') iRow.style.display = open ? '' : 'none';
        });
        BSGlobal.mGetPart(iElement.id, 'navigation-label').innerHTML = open ? '&#x25B2;' : '&#x25BC;';
    }
    cell.style.cursor = 'pointer';
    cell.addEventListener('click', function () { open = !open; show(); });
    show();
});
