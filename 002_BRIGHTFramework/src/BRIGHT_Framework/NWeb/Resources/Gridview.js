/* Gridview: pages the rows the server keeps for bs-settings-guid through the grid handler
   (Grid.bs?guid=&from=&count=&filter=&groups=) and draws them as a table. The handler sends each
   row once, so the script keeps every row it has loaded and asks only for the ones it lacks: pages
   back and a filter are drawn from the rows kept, with the rows the server still holds. A click on
   a cell the server marks (EventPostback) posts "TYPE|column|key|yes|group" back through the
   grid's hidden click field and button; EventRedirect navigates; a group's expand cell opens or
   closes the group, kept as "-key-" in the hidden group-states field. Settings.TableLoadAll shows
   all rows on one page; Settings.TableRowLoad runs for each row drawn (this: the row, iRow: its
   data). Cells take their look from Layouts and Colors (LayoutDefaultId, else the column's layout
   for the row's kind; LayoutBackgroundId; the cell's or row's ColorsId,
   else Settings.HeaderColor or RecordColor), the column's css classes (Header/Record/SummaryCss, RecordMouseOverCss while
   the pointer is over a record cell, RecordOutsideTargetCss where the cell has the colours'
   FontOutsideTarget), Width, RecordWordWrapYN and RecordMaximumLines; a group row its group's
   OverlapCss (OverlapMouseOverCss under the pointer); the selected record is outlined. Icons: the
   cell's ContentIcon (a group row's summary icon among them) and a record's RecordImagePath; a click on an icon runs
   EventIconCustom or the column's Record/Header/SummaryIconOnClick. */
BSGlobal.mRegister('Gridview', function (iElement) {
    var self = this, guid = BSGlobal.mGetSetting(iElement, 'guid');
    var json = JSON.parse(BSGlobal.mGetSetting(iElement, 'json') || '{}');
    var rowCount = parseInt(BSGlobal.mGetSetting(iElement, 'rows'), 10) || 0;
    var expanded = (BSGlobal.mGetSetting(iElement, 'groupids') || '').split(',').filter(function (iId) { return iId !== ''; }).map(Number);
    var pageSize = json.Settings && json.Settings.TableLoadAll ? Math.max(rowCount, 1) : 20, page = 0, filter = '', header = null, rows = {}, keys = [], complete = {};
    var table = document.createElement('table'), pager = document.createElement('div');
    table.className = 'sGridviewTable';
    pager.className = 'sGridviewPager';
    iElement.appendChild(table);
    iElement.appendChild(pager);

    function key() { return filter.toLowerCase() + '|' + expanded.join('|'); }
    function loaded(iKey) { return complete[iKey] || Object.keys(rows).length + 1 >= rowCount; }
    function matches(iRow) {
        if (iRow.RowType !== 'RECORD' || !filter) return true;
        return (iRow.Cells || []).filter(function (iCell) { return iCell.ContentValue !== undefined; })
            .map(function (iCell) { return iCell.ContentValue; }).join('\r\n').toLowerCase().indexOf(filter.toLowerCase()) >= 0;
    }
    function visible() {
        return Object.keys(rows).map(function (iIndex) { return rows[iIndex]; })
            .filter(function (iRow) { return matches(iRow) && (iRow.RowParent === undefined || expanded.indexOf(iRow.RowParent) >= 0); })
            .sort(function (iA, iB) { return iA.RowIndex - iB.RowIndex; });
    }
    function postback(iValue) {
        BSGlobal.mGetPart(iElement.id, 'common-postback-field').value = iValue;
        BSGlobal.mGetPart(iElement.id, 'common-postback-button').click();
    }
    function find(iList, iId) { return (iList || []).filter(function (iItem) { return iItem.GeneralGuid === iId; })[0]; }
    function rgb(iColor) { var context = document.createElement('canvas').getContext('2d'); context.fillStyle = iColor; return context.fillStyle; }
    function hover(iNode, iCss) {
        if (!iCss) return;
        iNode.addEventListener('mouseenter', function () { iNode.className += ' ' + iCss; });
        iNode.addEventListener('mouseleave', function () { iNode.className = iNode.className.replace(' ' + iCss, ''); });
    }
    /* A layout's alignment, borders and font; the background its BackgroundColor (0 default,
       1 light, 2 normal, 3 dark) picks from the colours, with their border and font colour. */
    function look(iNode, iLayout, iColors, iBackground) {
        var style = iNode.style, layout = iLayout || {}, shade = (iBackground || layout).BackgroundColor || 0;
        if (iColors) {
            style.backgroundColor = iColors[['BackgroundNormal', 'BackgroundLight', 'BackgroundNormal', 'BackgroundDark'][shade]] || '';
            style.borderColor = iColors.BorderColor || '';
            style.color = iColors.FontDefault || '';
        }
        style.textAlign = ['', 'left', 'center', 'right', 'justify'][layout.AlignHorizontal] || '';
        style.verticalAlign = ['', 'top', 'middle', 'bottom'][layout.AlignVertical] || '';
        ['Top', 'Right', 'Bottom', 'Left'].forEach(function (iSide) { if (layout['Border' + iSide]) style['border' + iSide] = '1px solid ' + layout.BorderColor; });
        if (layout.FontSize) style.fontSize = layout.FontSize + 'pt';
        if (layout.FontFamily) style.fontFamily = layout.FontFamily;
        if (layout.FontBold) style.fontWeight = 'bold';
        if (layout.FontItalic) style.fontStyle = 'italic';
        if (layout.FontUnderline) style.textDecoration = 'underline';
        if (layout.FontColor) style.color = layout.FontColor;
        if (layout.StringEllipses) { style.overflow = 'hidden'; style.textOverflow = 'ellipsis'; style.whiteSpace = 'nowrap'; }
    }
    function column(iId) { return (json.Columns || []).filter(function (iColumn) { return iColumn.GeneralId === iId; })[0] || {}; }
    function toggle(iRow) {
        var index = expanded.indexOf(iRow.RowIndex);
        if (index >= 0) expanded.splice(index, 1); else expanded.push(iRow.RowIndex);
        var states = BSGlobal.mGetPart(iElement.id, 'common-collapseexpand'), token = '-' + iRow.GroupKey + '-';
        states.value = index >= 0 ? states.value.split(token).join('') : states.value + token;
        self.mLoad(page);
    }
    function cell(iRow, iCell, iColors) {
        var td = document.createElement(iRow.RowType === 'HEADER' ? 'th' : 'td'), settings = column(iCell.ColumnId), colors = find(json.Colors, iCell.ColorsId || iColors);
        var kind = { HEADER: 'Header', RECORD: 'Record', GROUP: 'Summary', FOOTER: 'Summary' }[iRow.RowType] || '', record = iRow.RowType === 'RECORD';
        var iconScript = iCell.EventIconCustom || settings[kind + 'IconOnClick'];
        look(td, find(json.Layouts, iCell.LayoutDefaultId || settings[(iRow.RowType === 'FOOTER' ? 'Footer' : kind) + 'Layout']), colors, find(json.Layouts, iCell.LayoutBackgroundId));
        td.innerHTML = iCell.ContentValue === undefined ? '' : iCell.ContentValue;
        if (record && settings.RecordMaximumLines > 0) td.innerHTML = '<div style="overflow: hidden; line-height: 1.2em; max-height: ' + 1.2 * settings.RecordMaximumLines + 'em">' + td.innerHTML + '</div>';
        if (record) td.style.whiteSpace = settings.RecordWordWrapYN ? 'normal' : 'nowrap';
        if (settings.Width) td.style.width = settings.Width;
        if (iRow.RowType === 'HEADER' && settings.RecordTooltipTitle) td.title = settings.RecordTooltipTitle;
        if (iCell.TableColspan) td.colSpan = iCell.TableColspan;
        td.className = [settings[kind + 'Css'], iCell.CssClass, record && iCell.FontColor && colors && colors.FontOutsideTarget && rgb(iCell.FontColor) === rgb(colors.FontOutsideTarget) ? settings.RecordOutsideTargetCss : ''].filter(Boolean).join(' ');
        if (record) hover(td, settings.RecordMouseOverCss);
        if (record && settings.RecordImagePath) td.insertAdjacentHTML('beforeend', ' <img src="' + settings.RecordImagePath + '" />');
        if (iCell.FontColor) td.style.color = iCell.FontColor;
        if (iCell.FontBold) td.style.fontWeight = 'bold';
        if (iCell.TooltipValue) { var tooltip = document.createElement('div'); tooltip.innerHTML = iCell.TooltipValue; td.title = tooltip.textContent; }
        if (iCell.HeaderSorted) {
            var icon = json.Icons && json.Icons[iCell.HeaderDirection === 'DESCENDING' ? 'HeaderDescending' : 'HeaderAscending'];
            td.insertAdjacentHTML('beforeend', icon ? ' <img src="' + icon + '" />' : iCell.HeaderDirection === 'DESCENDING' ? ' &#9660;' : ' &#9650;');
        }
        if (iCell.ContentIcon) {
            var image = document.createElement('img');
            image.src = iCell.ContentIcon;
            image.setAttribute('bs-id', 'cell-icon');
            td.insertBefore(image, td.firstChild);
            if (iconScript && !iCell.EventPostback && !iCell.EventRedirect) image.addEventListener('click', function (iEvent) { new Function('iEvent', iconScript).call(td, iEvent); });
        }
        if (iCell.GroupColExp) {
            td.innerHTML = expanded.indexOf(iRow.RowIndex) >= 0 ? '&#9660;' : '&#9658;';
            td.style.cursor = 'pointer';
            td.addEventListener('click', function (iEvent) { iEvent.stopPropagation(); toggle(iRow); });
        }
        if (iCell.EventPostback || iCell.EventRedirect) {
            td.style.cursor = 'pointer';
            td.addEventListener('click', function (iEvent) {
                var onIcon = iEvent.target.getAttribute('bs-id') === 'cell-icon', script = onIcon ? iconScript : settings.RecordOnClick;
                if (script && new Function('iEvent', script).call(td, iEvent) === false) return;
                if (settings.RecordConfirm && iRow.RowType === 'RECORD' && !window.confirm(settings.RecordConfirm)) return;
                if (iCell.EventRedirect) { window.location.href = iCell.EventRedirect; return; }
                var target = iRow.RowType === 'GROUP' ? iRow.GroupKey : iRow.RecordKey;
                postback([iRow.RowType, iCell.ColumnId || '', target === undefined ? '' : target, onIcon ? 'yes' : '', iCell.GroupId || ''].join('|'));
            });
        }
        return td;
    }
    function row(iRow) {
        var tr = document.createElement('tr'), colors = iRow.ColorsId || (json.Settings || {})[{ HEADER: 'HeaderColor', RECORD: 'RecordColor' }[iRow.RowType]];
        var group = iRow.RowType === 'GROUP' && (json.Groups || []).filter(function (iGroup) { return (iRow.Cells || []).some(function (iCell) { return iCell.GroupId === iGroup.GeneralId; }); })[0];
        tr.className = 'sGridviewRow' + iRow.RowType + (group && group.OverlapCss ? ' ' + group.OverlapCss : '');
        if (group) hover(tr, group.OverlapMouseOverCss);
        if (iRow.RecordSelected) tr.setAttribute('bs-selected', 'true');
        look(tr, null, find(json.Colors, colors));
        BSGridviewTooltip(json, iRow, tr);
        (iRow.Cells || []).forEach(function (iCell) { tr.appendChild(cell(iRow, iCell, colors)); });
        if (json.Settings && json.Settings.TableRowLoad) new Function('iRow', json.Settings.TableRowLoad).call(tr, iRow);
        return tr;
    }
    function draw() {
        var list = visible(), known = loaded(key()) || (!filter && !expanded.length && (json.Groups || []).length === 0);
        var total = loaded(key()) ? list.length : rowCount - 1;
        table.innerHTML = '';
        if (header) table.appendChild(row(header));
        list.slice(page * pageSize, (page + 1) * pageSize).forEach(function (iRow) { table.appendChild(row(iRow)); });
        pager.innerHTML = '';
        [['<', page - 1], ['>', page + 1]].forEach(function (iLink, iIndex) {
            var button = document.createElement('button');
            button.type = 'button';
            button.textContent = iLink[0];
            button.disabled = iLink[1] < 0 || list.length <= iLink[1] * pageSize;
            button.setAttribute('bs-id', iIndex === 0 ? 'pager-previous' : 'pager-next');
            button.addEventListener('click', function () { self.mLoad(iLink[1]); });
            pager.appendChild(button);
        });
        var state = document.createElement('span');
        state.setAttribute('bs-id', 'pager-state');
        state.textContent = ' ' + (page + 1) + ' / ' + (known ? Math.max(1, Math.ceil(total / pageSize)) : '..') + ' ';
        pager.insertBefore(state, pager.lastChild);
    }
    /* Draws page iPage (from 0), first loading what the kept rows lack: one row past the page
       tells whether a next page follows. While every load so far had the same filter and groups,
       the rows kept are the first ones that match, and the server is asked only for the rest. */
    this.mLoad = function (iPage) {
        page = iPage;
        var list = visible(), need = (page + 1) * pageSize + 1, current = key();
        if (loaded(current) || list.length >= need) { draw(); return; }
        var same = keys.every(function (iKey) { return iKey === current; });
        var last = same && list.length ? list[list.length - 1].RowIndex + 1 : 0;
        var count = (same ? need - list.length : need) + (header ? 0 : 1);
        if (!list.length) table.innerHTML = '<tr><td>' + ((json.Settings && json.Settings.TableState) || '') + '</td></tr>';
        keys.push(current);
        var request = new XMLHttpRequest();
        request.open('GET', '/Grid.bs?guid=' + encodeURIComponent(guid) + '&from=' + last + '&count=' + count +
            (filter ? '&filter=' + encodeURIComponent(filter) : '') + '&groups=' + expanded.join('|'));
        request.onload = function () {
            var data = JSON.parse(request.responseText.replace(/^\uFEFF/, '') || '{}'), loaded = data.Rows || [];
            if (data.RowCount !== undefined) rowCount = data.RowCount;
            loaded.forEach(function (iRow) { if (iRow.RowType === 'HEADER') header = iRow; else rows[iRow.RowIndex] = iRow; });
            if (loaded.length < count) complete[current] = true;
            if (current === key() && page === iPage) draw();
        };
        request.send();
    };
    /* Shows only the rows whose text holds iFilter (case aside), from the first page. */
    this.mFilter = function (iFilter) {
        filter = iFilter || '';
        this.mLoad(0);
    };
    /* The export buttons post back in full; the file comes back into the hidden download frame. */
    this.mExport = function () {
        var form = document.forms[0];
        form.target = 'download';
        setTimeout(function () { form.target = ''; }, 1000);
        return true;
    };
    window.addEventListener('pagehide', function () { navigator.sendBeacon && navigator.sendBeacon('/Grid.bs?unload=' + encodeURIComponent(guid)); });
    BSGridviewFilter(this, iElement);
    BSGridviewExport(iElement);
    this.mLoad(0);
});
