/* FieldList: the server reads the user's choice back only from the list's hidden fields, each a
   row of bracketed keys "[k1][k2]": general-checked (the ticked items), general-selected (the item
   last clicked), general-orderby (the items in the order shown) and general-deleted. A click on
   the summary opens or closes the items; a click on an item ticks it (SINGLE: only that one) and
   selects it; the filter box narrows the items (by bs-settings-filter, else the title); the
   navigation moves the selected item up or down, deletes it, or ticks all, where its
   bs-settings-enable-navigation-* setting allows (add and edit post back to the server). Items
   loaded asynchronously (bs-settings-load-async) come from the grid handler by
   bs-settings-guid-unique (Grid.bs?guid=), which drops them when the page is left. */
BSGlobal.mRegister('FieldList', function (iElement) {
    BSField.call(this, iElement);
    var id = iElement.id, single = BSGlobal.mGetSetting(iElement, 'mode') === '0';
    function part(iId) { return BSGlobal.mGetPart(id, iId); }
    function setting(iName) { return BSGlobal.mGetSetting(iElement, iName) === 'true'; }
    var list = part('items-list'), items = Array.prototype.slice.call(list.children);
    var checked = part('general-checked'), selected = part('general-selected'), orderby = part('general-orderby'), deleted = part('general-deleted');
    var template = BSGlobal.mGetSetting(iElement, 'template');
    function token(iItem) { return '[' + iItem.getAttribute('bs-settings-key') + ']'; }
    function shown() { return items.filter(function (iItem) { return deleted.value.indexOf(token(iItem)) < 0; }); }
    function update() {
        var ticked = shown().filter(function (iItem) { return iItem.bsChecked; });
        checked.value = ticked.map(token).join('');
        orderby.value = Array.prototype.map.call(list.children, function (iItem) { return iItem; }).filter(function (iItem) { return shown().indexOf(iItem) >= 0; }).map(token).join('');
        var titles = ticked.map(function (iItem) { return iItem.getAttribute('bs-settings-title'); });
        part('summary-label').textContent = single ? (titles.length === 1 ? titles[0] : BSGlobal.mGetSetting(iElement, 'translation-choose') + '..') :
            titles.length === 1 ? '1 ' + BSGlobal.mGetSetting(iElement, 'translation-item') + ' (' + titles[0] + ')' : titles.length + ' ' + BSGlobal.mGetSetting(iElement, 'translation-items');
        items.forEach(BSFieldListItem.mUpdate.bind(null, iElement, selected.value));
    }
    function open(iOpen) {
        part('items').classList.toggle('sDefaultHide', !iOpen);
        part('summary-icon').src = BSGlobal.mGetSetting(iElement, iOpen ? 'icon-expanded' : 'icon-collapsed');
    }
    function setup(iItem, iChecked) {
        BSFieldListItem.mInit(iItem, template, iChecked, setting('enable-item-vertical'));
        iItem.addEventListener('click', function () {
            if (!setting('enabled')) return;
            if (single) items.forEach(function (iOther) { iOther.bsChecked = iOther === iItem; });
            else if (setting('enable-item-check')) iItem.bsChecked = !iItem.bsChecked;
            selected.value = token(iItem);
            update();
            if (single) open(false);
        });
    }
    items.forEach(function (iItem) { setup(iItem, checked.value.indexOf(token(iItem)) >= 0); });
    part('summary').addEventListener('click', function () { if (setting('enabled')) open(part('items').classList.contains('sDefaultHide')); });
    part('summary').style.cursor = 'pointer';
    if (!setting('enable-summary')) part('summary').style.display = 'none';
    part('filter').style.display = setting('enable-filter') ? '' : 'none';
    part('filter-state').style.display = 'none';
    part('filter-field').addEventListener('input', function () {
        var text = part('filter-field').value.toLowerCase();
        items.forEach(function (iItem) {
            var filter = iItem.getAttribute('bs-settings-filter') || iItem.getAttribute('bs-settings-title') || '';
            iItem.style.display = filter.toLowerCase().indexOf(text) >= 0 && shown().indexOf(iItem) >= 0 ? '' : 'none';
        });
        open(true);
    });
    function move(iStep) {
        var item = items.filter(function (iItem) { return token(iItem) === selected.value; })[0];
        var siblings = Array.prototype.slice.call(list.children), index = siblings.indexOf(item);
        if (!item || index + iStep < 0 || index + iStep >= siblings.length) return;
        list.insertBefore(item, iStep < 0 ? siblings[index - 1] : siblings[index + 1].nextSibling);
        update();
    }
    var navigation = { moveup: ['sort', function () { move(-1); }], movedown: ['sort', function () { move(1); }], add: ['add', null], edit: ['edit', null],
        'delete': ['delete', function () {
            var item = items.filter(function (iItem) { return token(iItem) === selected.value; })[0];
            if (!item || !window.confirm(BSGlobal.mGetSetting(iElement, 'translation-areusure') + '?')) return;
            deleted.value += token(item);
            item.bsChecked = false;
            item.style.display = 'none';
            selected.value = '';
            update();
        }] };
    Object.keys(navigation).forEach(function (iName) {
        var button = part('navigation-' + iName);
        if (!setting('enable-navigation-' + navigation[iName][0])) { button.style.display = 'none'; return; }
        if (navigation[iName][1]) button.addEventListener('click', function (iEvent) { iEvent.preventDefault(); navigation[iName][1](); });
    });
    if (setting('enable-navigation-checkall')) {
        var all = document.createElement('a');
        all.href = '#';
        all.setAttribute('bs-id', 'navigation-checkall');
        all.innerHTML = '&#10003;&#10003;';
        all.addEventListener('click', function (iEvent) {
            iEvent.preventDefault();
            var every = shown().every(function (iItem) { return iItem.bsChecked; });
            shown().forEach(function (iItem) { iItem.bsChecked = !every; });
            update();
        });
        part('navigation').appendChild(all);
    }
    open(!part('items').classList.contains('sDefaultHide'));
    update();
    if (!setting('load-async')) return;
    var guid = BSGlobal.mGetSetting(iElement, 'guid-unique'), request = new XMLHttpRequest();
    part('general-loading').style.display = '';
    request.open('GET', '/Grid.bs?guid=' + encodeURIComponent(guid));
    request.onload = function () {
        part('general-loading').style.display = 'none';
        (JSON.parse(request.responseText.replace(/^\uFEFF/, '') || '{}').Items || []).forEach(function (iData) {
            var item = document.createElement('div'), content = document.createElement('div');
            item.setAttribute('bs-settings-key', iData.Key);
            item.setAttribute('bs-settings-title', iData.Title);
            if (iData.Filter !== undefined) item.setAttribute('bs-settings-filter', iData.Filter);
            if (iData.Record !== undefined) item.setAttribute('bs-settings-record', JSON.stringify(iData.Record));
            content.innerHTML = iData.HtmlContent || '';
            item.appendChild(document.createElement('img'));
            item.appendChild(content);
            list.appendChild(item);
            items.push(item);
            setup(item, iData.Checked);
        });
        update();
    };
    request.send();
    window.addEventListener('pagehide', function () { navigator.sendBeacon && navigator.sendBeacon('/Grid.bs?unload=' + encodeURIComponent(guid)); });
});
