/* FieldTextboxArray: a list of values kept in the hidden content-field-hidden as "-|-v1-|-v2-|-"
   ("|" inside a value written "#|"), the form the server reads back; Enter in the box adds its
   text, a value's cross removes it, and the values are listed in the content-array table. */
BSGlobal.mRegister('FieldTextboxArray', function (iElement) {
    BSField.call(this, iElement);
    var hidden = BSGlobal.mGetPart(iElement.id, 'content-field-hidden'), input = BSGlobal.mGetPart(iElement.id, 'content-field-visible');
    var table = BSGlobal.mGetPart(iElement.id, 'content-array');
    var values = hidden.value.split('-|-').filter(Boolean).map(function (iValue) { return iValue.replace(/#\|/g, '|'); });
    function draw() {
        hidden.value = '-|-' + values.map(function (iValue) { return iValue.replace(/\|/g, '#|') + '-|-'; }).join('');
        table.innerHTML = '';
        values.forEach(function (iValue, iIndex) {
            var row = table.insertRow(), remove = row.insertCell(), text = row.insertCell();
            remove.innerHTML = '&#x2716;';
            remove.style.cursor = 'pointer';
            remove.addEventListener('click', function () { values.splice(iIndex, 1); draw(); });
            text.textContent = iValue;
        });
    }
    input.addEventListener('keydown', function (iEvent) {
        if (iEvent.key !== 'Enter') return;
        iEvent.preventDefault();
        if (input.value && values.indexOf(input.value) < 0) values.push(input.value);
        input.value = '';
        draw();
    });
    draw();
});
