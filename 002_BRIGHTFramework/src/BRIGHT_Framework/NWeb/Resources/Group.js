/* Group: mShow and mHide show and hide a popup group (with its popup wrapper); with
   bs-settings-enable-expand a click on the title or state icon collapses or expands the content and
   keeps the state in the hidden field the server reads back ("1" expanded, "0" collapsed). */
function BSGroup(iElement) {
    var wrapper = iElement.parentNode.className.indexOf('sGroupPopup') >= 0 ? iElement.parentNode : null;
    this.mShow = function () {
        if (wrapper) wrapper.style.display = 'block';
        iElement.style.display = 'block';
    };
    this.mHide = function () {
        if (wrapper) wrapper.style.display = 'none';
        else iElement.style.display = 'none';
    };
    if (BSGlobal.mGetSetting(iElement, 'enable-expand') !== 'true') return;
    var field = BSGlobal.mGetPart(iElement.id, 'expanded'), title = BSGlobal.mGetPart(iElement.id, 'title'), state = BSGlobal.mGetPart(iElement.id, 'state');
    function show() {
        var expanded = field.value === '1';
        Array.prototype.forEach.call(iElement.children, function (iChild) {
            if (iChild !== field && iChild !== title && iChild !== state) iChild.style.display = expanded ? '' : 'none';
        });
        state.src = BSGlobal.mGetSetting(iElement, expanded ? 'icon-expanded' : 'icon-collapsed');
        state.style.display = '';
    }
    function toggle() {
        field.value = field.value === '1' ? '0' : '1';
        show();
    }
    if (title) title.addEventListener('click', toggle);
    state.addEventListener('click', toggle);
    show();
}
BSGlobal.mRegister('Group', BSGroup);
