/* GridviewTooltip: with Settings.TooltipEnabled, a record row's tooltip lists the values the server
   sends for it (RecordTooltip), each under its column's RecordTooltipTitle, else its header. */
function BSGridviewTooltip(iJson, iRow, iTr) {
    if (!iJson.Settings || !iJson.Settings.TooltipEnabled || !iRow.RecordTooltip) return;
    iTr.title = iRow.RecordTooltip.map(function (iTooltip) {
        var column = (iJson.Columns || []).filter(function (iColumn) { return iColumn.GeneralId === iTooltip.ColumnId; })[0] || {}, text = document.createElement('div');
        text.innerHTML = iTooltip.Value || '';
        return (column.RecordTooltipTitle || column.HeaderTitle || '') + ': ' + text.textContent;
    }).join('\n');
}
