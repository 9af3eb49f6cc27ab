/* FieldFile: the server takes the posted files whose names start with "<popup panel id>_file_", so
   the add icon creates such a file input (in the form, which then posts as multipart) and opens
   it; the summary shows the chosen and the kept files. The arrow shows the kept files (rows with
   guid and url); a file's cross puts its guid into the hidden field-delete (";"-separated) after
   bs-settings-confirmmessage, and a click on its name opens it. */
BSGlobal.mRegister('FieldFile', function (iElement) {
    BSField.call(this, iElement);
    var id = iElement.id, popup = BSGlobal.mGetPart(id, 'popup-panel'), label = BSGlobal.mGetPart(id, 'summary-selection-label');
    var multiple = BSGlobal.mGetSetting(iElement, 'multipleenabled') === 'true', count = 0;
    var accept = (BSGlobal.mGetSetting(iElement, 'acceptedextensions') || '').split(';').filter(Boolean).map(function (iExtension) { return '.' + iExtension; }).join(',');
    var rows = Array.prototype.slice.call(BSGlobal.mGetPart(id, 'popup-table').rows).map(function (iRow) { return BSFieldFileItem(iElement, iRow, update); });
    function pending() { return Array.prototype.slice.call(popup.querySelectorAll('input[type=file]')).filter(function (iInput) { return iInput.files.length; }); }
    function update() {
        var names = pending().map(function (iInput) { return iInput.files[0].name; });
        if (multiple || !names.length) names = rows.filter(function (iRow) { return iRow.mIsKept(); }).map(function (iRow) { return iRow.mName(); }).concat(names);
        label.textContent = names.length ? names.join(', ') : label.bsEmpty;
    }
    label.bsEmpty = label.textContent;
    popup.style.display = 'none';
    if (iElement.closest('form')) iElement.closest('form').enctype = 'multipart/form-data';
    BSGlobal.mGetPart(id, 'summary-add-panel').style.cursor = 'pointer';
    BSGlobal.mGetPart(id, 'summary-add-panel').addEventListener('click', function () {
        if (BSGlobal.mGetSetting(iElement, 'enabled') !== 'true') return;
        var input = document.createElement('input');
        input.type = 'file';
        input.name = popup.id + '_file_' + count++;
        input.style.display = 'none';
        if (accept) input.accept = accept;
        input.addEventListener('change', function () {
            if (!multiple) pending().forEach(function (iOther) { if (iOther !== input) iOther.parentNode.removeChild(iOther); });
            update();
        });
        popup.appendChild(input);
        input.click();
    });
    BSGlobal.mGetPart(id, 'summary-icon').style.cursor = 'pointer';
    BSGlobal.mGetPart(id, 'summary-icon').addEventListener('click', function () { popup.style.display = popup.style.display === 'none' ? '' : 'none'; });
    update();
});
