/* FieldTextboxEditor: the editable content-holder is what the user types in; its HTML goes into
   the box the server reads back (content-field-visible, hidden here) on each change. The
   navigation buttons B, U and I make the selected text bold, underlined or italic. */
BSGlobal.mRegister('FieldTextboxEditor', function (iElement) {
    BSField.call(this, iElement);
    var holder = BSGlobal.mGetPart(iElement.id, 'content-holder'), input = BSGlobal.mGetPart(iElement.id, 'content-field-visible');
    if (!holder) return;
    input.style.display = 'none';
    function update() { input.value = holder.innerHTML; }
    holder.addEventListener('input', update);
    [['navigation-bold', 'bold'], ['navigation-underline', 'underline'], ['navigation-italic', 'italic']].forEach(function (iButton) {
        var button = BSGlobal.mGetPart(iElement.id, iButton[0]);
        if (button) button.addEventListener('mousedown', function (iEvent) {
            iEvent.preventDefault();
            document.execCommand(iButton[1]);
            update();
        });
    });
    update();
});
