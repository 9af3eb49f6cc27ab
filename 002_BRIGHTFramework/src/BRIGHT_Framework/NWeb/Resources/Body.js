/* Body: posts the browser window's size back in the page's client-size fields. */
BSGlobal.mRegister('Body', function (iElement) {
    function update() {
        var width = BSGlobal.mGetPart(iElement.id, 'clientwidth'), height = BSGlobal.mGetPart(iElement.id, 'clientheight');
        if (width) width.value = window.innerWidth;
        if (height) height.value = window.innerHeight;
    }
    update();
    window.addEventListener('resize', update);
});
