/* FieldDateTimeDatePickerItem: one day of the date picker, drawn by its DateEnabled (grey when
   not), DatePrefered (bold) and whether it is the chosen day. */
var BSFieldDateTimeDatePickerItem = {
    mUpdate: function (iDay, iSelected) {
        iDay.style.textAlign = 'center';
        iDay.style.cursor = iDay.getAttribute('DateEnabled') === 'true' ? 'pointer' : 'default';
        iDay.style.color = iDay.getAttribute('DateEnabled') === 'true' ? '' : '#aaa';
        iDay.style.fontWeight = iDay.getAttribute('DatePrefered') === 'true' ? 'bold' : '';
        iDay.style.background = iSelected ? '#cde' : '';
        if (iSelected) iDay.setAttribute('DateSelected', 'true'); else iDay.setAttribute('DateSelected', 'false');
    }
};
