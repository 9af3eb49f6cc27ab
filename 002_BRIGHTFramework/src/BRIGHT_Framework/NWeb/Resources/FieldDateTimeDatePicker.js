/* FieldDateTimeDatePicker: the strip of days (hidden until the script shows it) in its panel
   bs-settings MinWidth wide; the arrows scroll it; a click on an enabled day puts its DateValue
   (yyyyMMddHHmmss) into the hidden picker-field the server reads back and shows the day's remark.
   With bs-settings-fieldfrom, a day chosen in that picker moves this one's choice to the same day
   or later. mDisableTextSelection keeps the strip's text from being selected while clicking. */
function mDisableTextSelection(iEvent) {
    return BSEvent.mCancel(iEvent);
}
BSGlobal.mRegister('FieldDateTimeDatePicker', function (iElement) {
    BSField.call(this, iElement);
    var self = this, id = iElement.id, field = BSGlobal.mGetPart(id, 'picker-field'), panel = BSGlobal.mGetPart(id, 'picker-content-panel');
    var remark = BSGlobal.mGetPart(id, 'picker-remark'), days = Array.prototype.slice.call(BSGlobal.mGetPart(id, 'picker-content-tablerow').cells);
    panel.style.overflow = 'hidden';
    panel.style.width = (parseInt(iElement.getAttribute('MinWidth'), 10) || 280) + 'px';
    BSGlobal.mGetPart(id, 'picker-content-table').style.display = '';
    [['picker-navigation-left', -280], ['picker-navigation-right', 280]].forEach(function (iNavigation) {
        var arrow = BSGlobal.mGetPart(id, iNavigation[0]);
        arrow.style.cursor = 'pointer';
        arrow.addEventListener('click', function () { panel.scrollLeft += iNavigation[1]; });
    });
    this.mSelect = function (iDay) {
        field.value = iDay.getAttribute('DateValue');
        days.forEach(function (iOther) { BSFieldDateTimeDatePickerItem.mUpdate(iOther, iOther === iDay); });
        remark.textContent = iDay.getAttribute('DateRemark') || '';
        remark.parentNode.style.display = remark.textContent ? '' : 'none';
        iElement.dispatchEvent(new CustomEvent('bs-change', { detail: field.value }));
    };
    days.forEach(function (iDay) {
        var selected = iDay.getAttribute('DateSelected') === 'true';
        BSFieldDateTimeDatePickerItem.mUpdate(iDay, selected);
        if (selected) panel.scrollLeft = Math.max(0, iDay.offsetLeft - 40);
        iDay.addEventListener('click', function () {
            if (iDay.getAttribute('DateEnabled') === 'true' && BSGlobal.mGetSetting(iElement, 'enabled') === 'true') self.mSelect(iDay);
        });
    });
    var from = document.getElementById(BSGlobal.mGetSetting(iElement, 'fieldfrom') || '');
    if (from) from.addEventListener('bs-change', function (iEvent) {
        if (field.value >= iEvent.detail) return;
        var later = days.filter(function (iDay) { return iDay.getAttribute('DateEnabled') === 'true' && iDay.getAttribute('DateValue') >= iEvent.detail; })[0];
        if (later) self.mSelect(later);
    });
});
