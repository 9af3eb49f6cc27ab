/* Fields: what every form field does (BSField; the fields with a script of their own call it
   first): its title (bs-settings-title) as a label above it; the focus style while one of its
   inputs has the focus; bs-settings-focus puts the focus on its input (bs-focus); with
   bs-settings-autopostback a change runs bs-settings-postback; Enter clicks the control
   bs-settings-enter-control names; bs-settings-keyboard-mode opens the on-screen keyboard
   (BSKeyboard). */
function BSField(iElement) {
    var title = BSGlobal.mGetSetting(iElement, 'title');
    if (title) {
        var label = document.createElement('label');
        label.className = 'sFieldTitle';
        label.textContent = title;
        iElement.parentNode.insertBefore(label, iElement);
    }
    if (/\bsFieldGeneralStyle\b/.test(iElement.className)) {
        iElement.addEventListener('focusin', function () { iElement.classList.add('sFieldGeneralStyleFocus'); });
        iElement.addEventListener('focusout', function () { iElement.classList.remove('sFieldGeneralStyleFocus'); });
    }
    var input = document.querySelector('[bs-master="' + iElement.id + '"][bs-focus="1"]');
    if (BSGlobal.mGetSetting(iElement, 'focus') === 'true' && input) input.focus();
    var postback = BSGlobal.mGetSetting(iElement, 'postback');
    if (BSGlobal.mGetSetting(iElement, 'autopostback') === 'true' && postback) {
        iElement.addEventListener('change', function () { new Function(postback).call(iElement); });
    }
    var enter = BSGlobal.mGetSetting(iElement, 'enter-control');
    if (enter) {
        iElement.addEventListener('keydown', function (iEvent) {
            var control = document.getElementById(enter);
            if (iEvent.key !== 'Enter' || !control || iEvent.target.tagName === 'TEXTAREA') return;
            iEvent.preventDefault();
            control.click();
        });
    }
    BSKeyboard(iElement);
}
['Field', 'FieldTextbox', 'FieldTextboxPassword', 'FieldDateTimeCommon'].forEach(function (iClass) {
    BSGlobal.mRegister(iClass, BSField);
});
