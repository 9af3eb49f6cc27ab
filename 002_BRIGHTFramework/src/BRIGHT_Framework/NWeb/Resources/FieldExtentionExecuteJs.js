/* FieldExtentionExecuteJs: runs the page's function bs-settings-javascript-method (registered by
   the server as a startup script) on bs-settings-javascript-event (default "blur") in any field
   of bs-settings-observablefields ("id,id;id": groups of field ids). */
BSGlobal.mRegister('FieldExtentionExecuteJs', function (iElement) {
    var method = BSGlobal.mGetSetting(iElement, 'javascript-method'), event = BSGlobal.mGetSetting(iElement, 'javascript-event') || 'blur';
    (BSGlobal.mGetSetting(iElement, 'observablefields') || '').split(/[;,]/).filter(Boolean).forEach(function (iId) {
        var field = document.getElementById(iId);
        if (field) field.addEventListener(event, function () { if (typeof window[method] === 'function') window[method](); }, true);
    });
});
