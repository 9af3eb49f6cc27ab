/* NavigationButton: a click runs the confirm and custom script, then navigates or clicks the hidden
   submit button that raises the server's Click. */
BSGlobal.mRegister('NavigationButton', function (iElement) {
    var button = BSGlobal.mGetPart(iElement.id, 'button');
    iElement.style.cursor = 'pointer';
    iElement.addEventListener('click', function (iEvent) {
        if (iEvent.target === button || BSGlobal.mGetSetting(iElement, 'enabled') === 'false') return;
        var confirmText = BSGlobal.mGetSetting(iElement, 'script-confirm');
        if (confirmText && !window.confirm(confirmText)) return;
        var script = BSGlobal.mGetSetting(iElement, 'script-custom');
        if (script && new Function('iEvent', script).call(iElement, iEvent) === false) return;
        var url = BSGlobal.mGetSetting(iElement, 'navigate-url');
        if (url) {
            if (BSGlobal.mGetSetting(iElement, 'navigate-target') === '1') window.open(url); else window.location.href = url;
        } else if (button) {
            button.click();
        }
    });
});
