/* Fields: each form field shows its title (bs-settings-title) as a label above it. */
var BSFieldClasses = ['FieldTextbox', 'FieldNumber', 'FieldCheckbox', 'FieldList', 'FieldDateTime', 'FieldColor', 'FieldFile', 'FieldTranslation'];
BSFieldClasses.forEach(function (iClass) {
    BSGlobal.mRegister(iClass, function (iElement) {
        var title = BSGlobal.mGetSetting(iElement, 'title');
        if (!title) return;
        var label = document.createElement('label');
        label.className = 'sFieldTitle';
        label.textContent = title;
        iElement.parentNode.insertBefore(label, iElement);
    });
});
