/* Message: a popup the server fills; shown while bs-settings-visible is true, closed (with its
   popup wrapper) by OK or a click on the message; Yes and No post back through their buttons. */
BSGlobal.mRegister('Message', function (iElement) {
    BSGroup.call(this, iElement);
    var self = this;
    if (BSGlobal.mGetSetting(iElement, 'visible') !== 'true') return;
    this.mShow();
    if (iElement.style.position === 'fixed') {
        iElement.style.left = '50%';
        iElement.style.top = '30%';
        iElement.style.transform = 'translate(-50%, -50%)';
        iElement.style.zIndex = '10';
        iElement.style.background = '#fff';
    }
    /* OK's own script cancels its click, so OK closes the message from a listener of its own. */
    var ok = BSGlobal.mGetPart(iElement.id, 'button-ok');
    if (ok) ok.addEventListener('click', function () { self.mHide(); });
    iElement.addEventListener('click', function () { self.mHide(); });
});
