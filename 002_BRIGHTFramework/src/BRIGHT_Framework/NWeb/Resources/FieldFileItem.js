/* FieldFileItem: one kept file of a file field (a row with guid and url): its cross marks it
   deleted in the field's hidden field-delete, its name opens it. */
function BSFieldFileItem(iField, iRow, iChanged) {
    var kept = true, deleted = BSGlobal.mGetPart(iField.id, 'field-delete');
    iRow.cells[0].style.cursor = 'pointer';
    iRow.cells[0].addEventListener('click', function () {
        if (!window.confirm(BSGlobal.mGetSetting(iField, 'confirmmessage'))) return;
        deleted.value += iRow.getAttribute('guid') + ';';
        kept = false;
        iRow.style.display = 'none';
        iChanged();
    });
    iRow.cells[1].style.cursor = 'pointer';
    iRow.cells[1].addEventListener('click', function () { window.open(iRow.getAttribute('url')); });
    return {
        mIsKept: function () { return kept; },
        mName: function () { return iRow.cells[1].textContent.trim(); }
    };
}
