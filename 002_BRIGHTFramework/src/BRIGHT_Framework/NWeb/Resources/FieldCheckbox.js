/* FieldCheckbox: the state image (imageOn / imageOff) stands for the hidden checkbox the server
   reads back (state-field); a click on the image or the description ticks or unticks it. */
BSGlobal.mRegister('FieldCheckbox', function (iElement) {
    BSField.call(this, iElement);
    var box = BSGlobal.mGetPart(iElement.id, 'state-field'), image = BSGlobal.mGetPart(iElement.id, 'state-image');
    var description = BSGlobal.mGetPart(iElement.id, 'description');
    function show() { image.src = image.getAttribute(box.checked ? 'imageOn' : 'imageOff'); }
    function toggle() {
        if (BSGlobal.mGetSetting(iElement, 'enabled') !== 'true') return;
        box.checked = !box.checked;
        show();
        box.dispatchEvent(new Event('change', { bubbles: true }));
    }
    box.style.display = 'none';
    image.style.cursor = 'pointer';
    image.addEventListener('click', toggle);
    if (description) description.addEventListener('click', toggle);
    show();
});
