/* Body: posts the browser window's size back in the page's client-size fields; reports the device
   type (cdt) and script errors (e) to the page handler, and calls it every minute while
   bs-settings-enablekeepalive is true; a partial update that fails shows
   bs-settings-translation-failedtoloadpage; with bs-settings-isentertotab, Enter in a field moves
   on to the next field instead of submitting the form. */
BSGlobal.mRegister('Body', function (iElement) {
    function update() {
        var width = BSGlobal.mGetPart(iElement.id, 'clientwidth'), height = BSGlobal.mGetPart(iElement.id, 'clientheight');
        if (width) width.value = window.innerWidth;
        if (height) height.value = window.innerHeight;
    }
    function post(iData) {
        var request = new XMLHttpRequest();
        request.open('POST', '/Page.bs');
        request.setRequestHeader('Content-Type', 'application/x-www-form-urlencoded');
        request.send(iData || '');
    }
    update();
    window.addEventListener('resize', update);
    if (BSGlobal.mGetSetting(iElement, 'client-devicefixed') !== 'true') {
        /* EDeviceType: 1 DESKTOP, 2 TABLET, 3 PHONE */
        var agent = navigator.userAgent;
        post('cdt=' + (/iPad|Tablet/i.test(agent) ? 2 : /Mobi|Android|iPhone/i.test(agent) ? 3 : 1));
    }
    window.addEventListener('error', function (iEvent) { post('e=' + encodeURIComponent(iEvent.message + ' (' + iEvent.filename + ':' + iEvent.lineno + ')')); });
    if (BSGlobal.mGetSetting(iElement, 'enablekeepalive') === 'true') setInterval(post, 60000);
    if (typeof Sys !== 'undefined' && Sys.WebForms) Sys.WebForms.PageRequestManager.getInstance().add_endRequest(function (iSender, iArgs) {
        if (!iArgs.get_error()) return;
        iArgs.set_errorHandled(true);
        window.alert(BSGlobal.mGetSetting(iElement, 'translation-failedtoloadpage'));
    });
    if (BSGlobal.mGetSetting(iElement, 'isentertotab') === 'true') {
        iElement.addEventListener('keydown', function (iEvent) {
            var target = iEvent.target;
            if (iEvent.defaultPrevented || iEvent.key !== 'Enter' || target.tagName !== 'INPUT' || /^(submit|button|image|file|checkbox|radio)$/.test(target.type)) return;
            var fields = Array.prototype.filter.call(document.querySelectorAll('input, select, textarea, [contenteditable="true"]'), function (iField) {
                return iField.type !== 'hidden' && !iField.disabled && iField.tabIndex >= 0 && iField.offsetParent !== null;
            });
            var next = fields[fields.indexOf(target) + 1];
            iEvent.preventDefault();
            if (next) next.focus();
        });
    }
});
