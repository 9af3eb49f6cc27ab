/* FieldColor: the result swatch (result-panel) shows the colour typed in result-field (six hex
   digits, posted back as typed); a click in the pallete (bs-id picker-pallete-background: hue
   from left to right, saturation from top to bottom) or in the darkness bar (top light, bottom
   dark) writes the chosen colour into the field; result-example shows it too. */
BSGlobal.mRegister('FieldColor', function (iElement) {
    BSField.call(this, iElement);
    var id = iElement.id, field = BSGlobal.mGetPart(id, 'result-field'), hsv = [0, 1, 1];
    if (!field) return;
    function part(iId) { return BSGlobal.mGetPart(id, iId); }
    function show() {
        var color = /^[0-9a-f]{6}$/i.test(field.value) ? '#' + field.value : '';
        part('result-panel').style.background = color;
        part('result-example').style.background = color;
    }
    function write() {
        var h = hsv[0] * 6, c = hsv[2] * hsv[1], x = c * (1 - Math.abs(h % 2 - 1)), m = hsv[2] - c;
        var rgb = [[c, x, 0], [x, c, 0], [0, c, x], [0, x, c], [x, 0, c], [c, 0, x]][Math.floor(h) % 6];
        field.value = rgb.map(function (iPart) { return ('0' + Math.round((iPart + m) * 255).toString(16)).slice(-2); }).join('').toUpperCase();
        show();
    }
    function pick(iPart, iHandler) {
        part(iPart).addEventListener('click', function (iEvent) {
            var box = part(iPart).getBoundingClientRect();
            iHandler((iEvent.clientX - box.left) / (box.width || 1), (iEvent.clientY - box.top) / (box.height || 1));
            write();
        });
    }
    pick('picker-pallete-background', function (iX, iY) { hsv[0] = Math.min(iX, 0.999); hsv[1] = 1 - iY; });
    pick('picker-darkness-background', function (iX, iY) { hsv[2] = 1 - iY; });
    field.addEventListener('input', show);
    show();
});
