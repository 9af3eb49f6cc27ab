/* Gridview: pages the rows the server keeps for bs-settings-guid through the grid handler
   (Grid.bs?guid=&from=&count=), draws them as a table, and sends the exports to the hidden frame. */
BSGlobal.mRegister('Gridview', function (iElement) {
    var self = this, guid = BSGlobal.mGetSetting(iElement, 'guid');
    var json = JSON.parse(BSGlobal.mGetSetting(iElement, 'json') || '{}');
    var rowCount = parseInt(BSGlobal.mGetSetting(iElement, 'rows'), 10) || 0;
    var pageSize = 20, page = 0, header = null;
    var table = document.createElement('table'), pager = document.createElement('div');
    table.className = 'sGridviewTable';
    pager.className = 'sGridviewPager';
    iElement.appendChild(table);
    iElement.appendChild(pager);

    function row(iRow) {
        var tr = document.createElement('tr');
        tr.className = 'sGridviewRow' + iRow.RowType;
        (iRow.Cells || []).forEach(function (iCell) {
            var td = document.createElement(iRow.RowType === 'HEADER' ? 'th' : 'td');
            td.textContent = iCell.ContentValue === undefined || iCell.ContentValue === null ? '' : iCell.ContentValue;
            if (iCell.ColumnSpan) td.colSpan = iCell.ColumnSpan;
            tr.appendChild(td);
        });
        return tr;
    }
    function pages() { return Math.max(1, Math.ceil((rowCount - 1) / pageSize)); }
    function draw(iRows) {
        table.innerHTML = '';
        iRows.forEach(function (iRow) { if (iRow.RowType === 'HEADER') header = iRow; });
        if (header) table.appendChild(row(header));
        iRows.forEach(function (iRow) { if (iRow.RowType !== 'HEADER') table.appendChild(row(iRow)); });
        pager.innerHTML = '';
        [['<', page - 1], ['>', page + 1]].forEach(function (iLink, iIndex) {
            var button = document.createElement('button');
            button.type = 'button';
            button.textContent = iLink[0];
            button.disabled = iLink[1] < 0 || iLink[1] >= pages();
            button.setAttribute('bs-id', iIndex === 0 ? 'pager-previous' : 'pager-next');
            button.addEventListener('click', function () { self.mLoad(iLink[1]); });
            pager.appendChild(button);
        });
        var state = document.createElement('span');
        state.setAttribute('bs-id', 'pager-state');
        state.textContent = ' ' + (page + 1) + ' / ' + pages() + ' ';
        pager.insertBefore(state, pager.lastChild);
    }
    this.mLoad = function (iPage) {
        page = iPage;
        table.innerHTML = '<tr><td>' + ((json.Settings && json.Settings.TableState) || '') + '</td></tr>';
        var from = header ? 1 + page * pageSize : 0, count = header ? pageSize : pageSize + 1;
        var request = new XMLHttpRequest();
        request.open('GET', '/Grid.bs?guid=' + encodeURIComponent(guid) + '&from=' + from + '&count=' + count);
        request.onload = function () {
            var data = JSON.parse(request.responseText.replace(/^\uFEFF/, '') || '{}');
            rowCount = data.RowCount;
            draw(data.Rows || []);
        };
        request.send();
    };
    /* The export buttons post back in full; the file comes back into the hidden download frame. */
    this.mExport = function () {
        var form = document.forms[0];
        form.target = 'download';
        setTimeout(function () { form.target = ''; }, 1000);
        return true;
    };
    window.addEventListener('pagehide', function () { navigator.sendBeacon && navigator.sendBeacon('/Grid.bs?unload=' + encodeURIComponent(guid)); });
    this.mLoad(0);
});
