/* Chartview: asks the chart handler (Chart.bs?guid=&width=&height=) for the picture of the chart the
   server keeps under bs-settings-guid, at the element's size, and shows it with its image map
   (each point's tooltip). Without data the server writes no guid and the element stays empty. */
BSGlobal.mRegister('Chartview', function (iElement) {
    var guid = BSGlobal.mGetSetting(iElement, 'guid');
    if (!guid) return;
    var request = new XMLHttpRequest();
    request.open('GET', '/Chart.bs?guid=' + encodeURIComponent(guid) + '&width=' + iElement.clientWidth + '&height=' + iElement.clientHeight);
    request.onload = function () {
        if (!request.responseText) return;
        var data = JSON.parse(request.responseText.replace(/^\uFEFF/, '')), image = document.createElement('img');
        image.src = data.path;
        image.useMap = '#' + guid;
        iElement.innerHTML = data.usemap;
        iElement.appendChild(image);
    };
    request.send();
});
