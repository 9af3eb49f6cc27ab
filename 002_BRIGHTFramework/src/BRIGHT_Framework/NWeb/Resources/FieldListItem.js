/* FieldListItem: one item of a list (bs-settings-key, bs-settings-title, bs-settings-record): its
   content from the list's template (bs-settings-template, elements with data-content="member"
   filled from the record) where it has a record, its tick icon, and its look while selected. */
var BSFieldListItem = {
    mInit: function (iItem, iTemplate, iChecked, iVertical) {
        var record = iItem.getAttribute('bs-settings-record');
        if (iTemplate && record) {
            var content = iItem.children[1], values = JSON.parse(record);
            content.innerHTML = iTemplate;
            Array.prototype.forEach.call(content.querySelectorAll('[data-content]'), function (iField) {
                var value = values[iField.getAttribute('data-content')];
                iField.textContent = value === undefined || value === null ? '' : value;
            });
        }
        iItem.bsChecked = iChecked;
        iItem.style.cursor = 'pointer';
        iItem.style.padding = '2px 6px';
        iItem.style.display = iVertical ? 'block' : 'inline-block';
        iItem.children[1].style.display = 'inline-block';
    },
    mUpdate: function (iList, iSelected, iItem) {
        var icon = iItem.children[0];
        icon.src = BSGlobal.mGetSetting(iList, iItem.bsChecked ? 'icon-checked' : 'icon-unchecked');
        icon.style.display = BSGlobal.mGetSetting(iList, 'enable-item-check') === 'true' ? '' : 'none';
        iItem.style.outline = '[' + iItem.getAttribute('bs-settings-key') + ']' === iSelected ? '1px dotted #555' : '';
    }
};
