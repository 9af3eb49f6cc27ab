/* FieldNumber: with bs-settings-enable-popup-mobile on a phone or tablet, the field opens its popup
   (popup-block over popup-background) when it gets the focus and is typed in there
   (popup-content); Select keeps the value typed, Cancel puts back the one before; both close it. */
BSGlobal.mRegister('FieldNumber', function (iElement) {
    BSField.call(this, iElement);
    function part(iId) { return BSGlobal.mGetPart(iElement.id, iId); }
    if (BSGlobal.mGetSetting(iElement, 'enable-popup-mobile') !== 'true' || !/iPad|Tablet|Mobi|Android|iPhone/i.test(navigator.userAgent)) return;
    var field = part('field'), home = field.parentNode, next = field.nextSibling, before = '';
    function show(iOpen) {
        part('popup-block').style.display = part('popup-background').style.display = iOpen ? 'block' : 'none';
        if (iOpen) part('popup-content').appendChild(field); else home.insertBefore(field, next);
    }
    field.addEventListener('focus', function () {
        if (field.parentNode !== home) return;
        before = field.value;
        show(true);
        field.focus();
    });
    part('popup-select').addEventListener('click', function () { show(false); });
    part('popup-close').addEventListener('click', function () { field.value = before; show(false); });
});
