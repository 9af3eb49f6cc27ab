/* GridviewTableCell: drawn by Gridview.js (table, rows, cells and their tooltips from the grid handler's JSON). */
