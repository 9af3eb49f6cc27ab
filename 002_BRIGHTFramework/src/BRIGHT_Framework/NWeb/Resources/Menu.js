/* NavigationMenu: draws the items of bs-settings-json as links, each with its icon; a postback item
   posts its Id back to the menu (Settings.Id, its UniqueID). The colours of Settings.Style (an
   item's own Style where it has one) paint the links: Main* the first level, Sub* the levels
   below; the background's On colours while the pointer is over a link. */
BSGlobal.mRegister('NavigationMenu', function (iElement) {
    var json = JSON.parse(iElement.getAttribute('bs-settings-json') || '{}'), settings = json.Settings || {};
    function paint(iLink, iStyle, iMain) {
        var level = iMain ? 'Main' : 'Sub', from = iMain ? 'MainBackgroundColorFrom' : 'SubBackgroundColor', until = iMain ? 'MainBackgroundColorUntil' : 'SubBackgroundColor';
        function background(iState) { if (iStyle[from + iState]) iLink.style.background = 'linear-gradient(' + iStyle[from + iState] + ', ' + (iStyle[until + iState] || iStyle[from + iState]) + ')'; }
        if (iStyle[level + 'FontColor']) iLink.style.color = iStyle[level + 'FontColor'];
        if (iStyle[level + 'BorderColor']) iLink.style.border = '1px solid ' + iStyle[level + 'BorderColor'];
        if (iMain && iStyle.MainBorderRadius) iLink.style.borderRadius = iStyle.MainBorderRadius + 'px';
        background('Off');
        iLink.addEventListener('mouseenter', function () { background('On'); });
        iLink.addEventListener('mouseleave', function () { background('Off'); });
    }
    function add(iParent, iItems, iMain) {
        var list = document.createElement('ul');
        (iItems || []).forEach(function (iItem) {
            var entry = document.createElement('li'), link = document.createElement('a');
            link.textContent = iItem.Title || '';
            link.className = iItem.Active ? 'sNavigationMenuActive' : '';
            if (iItem.Icon) link.insertAdjacentHTML('afterbegin', '<img src="' + iItem.Icon.replace(/"/g, '&quot;') + '" /> ');
            if (iItem.Url) link.href = iItem.Url;
            if (iItem.Postback) link.addEventListener('click', function (iEvent) { iEvent.preventDefault(); __doPostBack(settings.Id, iItem.Id); });
            paint(link, iItem.Style || settings.Style || {}, iMain);
            entry.appendChild(link);
            if (iItem.Items && iItem.Items.length) add(entry, iItem.Items, false);
            list.appendChild(entry);
        });
        iParent.appendChild(list);
    }
    add(iElement, json.Items, true);
});
