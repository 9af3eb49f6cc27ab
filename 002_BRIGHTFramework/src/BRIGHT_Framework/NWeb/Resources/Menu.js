/* NavigationMenu: draws the items of bs-settings-json as links; a postback item posts its Id back. */
BSGlobal.mRegister('NavigationMenu', function (iElement) {
    var json = JSON.parse(iElement.getAttribute('bs-settings-json') || '{}');
    function add(iParent, iItems) {
        var list = document.createElement('ul');
        (iItems || []).forEach(function (iItem) {
            var entry = document.createElement('li'), link = document.createElement('a');
            link.textContent = iItem.Title || '';
            link.className = iItem.Active ? 'sNavigationMenuActive' : '';
            if (iItem.Url) link.href = iItem.Url;
            if (iItem.Postback) link.addEventListener('click', function (iEvent) { iEvent.preventDefault(); __doPostBack(iElement.id.replace(/_/g, '$'), iItem.Id); });
            entry.appendChild(link);
            if (iItem.Items && iItem.Items.length) add(entry, iItem.Items);
            list.appendChild(entry);
        });
        iParent.appendChild(list);
    }
    add(iElement, json.Items);
});
