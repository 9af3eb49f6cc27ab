/* Message: a popup the server fills; shown while bs-settings-visible is true, closed by its buttons. */
BSGlobal.mRegister('Message', function (iElement) {
    if (BSGlobal.mGetSetting(iElement, 'visible') !== 'true') return;
    iElement.style.display = 'block';
    if (iElement.parentNode.className.indexOf('sGroupPopup') >= 0) iElement.parentNode.style.display = 'block';
    if (iElement.style.position === 'fixed') {
        iElement.style.left = '50%';
        iElement.style.top = '30%';
        iElement.style.transform = 'translate(-50%, -50%)';
        iElement.style.zIndex = '10';
    }
    var ok = BSGlobal.mGetPart(iElement.id, 'button-ok');
    if (ok) ok.addEventListener('click', function () { iElement.style.display = 'none'; });
    iElement.addEventListener('click', function () { iElement.style.display = 'none'; });
});
