/* BSKeyboard: a field whose bs-settings-keyboard-mode is NUMERIC (1) opens the on-screen keyboard
   (jquery-keyboard: digits, the field's bs-settings-seperator, backspace) in the control
   bs-settings-keyboard-holder names, else below the field, while one of its inputs has the
   focus; its keys type into that input. */
function BSKeyboard(iElement) {
    if (BSGlobal.mGetSetting(iElement, 'keyboard-mode') !== '1') return;
    var holder = document.getElementById(BSGlobal.mGetSetting(iElement, 'keyboard-holder') || '') || iElement.parentNode.insertBefore(document.createElement('div'), iElement.nextSibling);
    var board = document.createElement('div'), input = null, separator = BSGlobal.mGetSetting(iElement, 'seperator');
    board.setAttribute('bs-id', 'keyboard');
    board.style.display = 'none';
    holder.appendChild(board);
    jQuery(board).keyboard({ keyboard: [['7', '8', '9'], ['4', '5', '6'], ['1', '2', '3'], ['0'].concat(separator ? [separator] : [], [{ text: '<', name: 'backSpace' }])], plugin: function (iBoard) {
        iBoard.keyboard('bind', 'print', function (iEvent, iKey) {
            if (!input) return;
            input.value = iKey.key.name === 'backSpace' ? input.value.slice(0, -1) : input.value + iKey.text;
            input.dispatchEvent(new Event('input', { bubbles: true }));
        });
    } });
    board.addEventListener('mousedown', function (iEvent) { iEvent.preventDefault(); });
    iElement.addEventListener('focusin', function (iEvent) { if (/INPUT|TEXTAREA/.test(iEvent.target.tagName)) { input = iEvent.target; board.style.display = ''; } });
    iElement.addEventListener('focusout', function () { board.style.display = 'none'; });
}
