/* Map: loads the Google Maps script with bs-settings-google-api-key (once, calling back
   BSMap<bs-settings-unique-map-id>) and shows bs-settings-lat / -lng with a marker named
   bs-settings-marker-name in the map element, unless bs-settings-not-found; with
   bs-settings-full-height the map takes the window's height. */
BSGlobal.mRegister('Map', function (iElement) {
    var map = BSGlobal.mGetPart(iElement.id, 'map'), callback = 'BSMap' + BSGlobal.mGetSetting(iElement, 'unique-map-id');
    map.style.height = BSGlobal.mGetSetting(iElement, 'full-height') === 'true' ? window.innerHeight + 'px' : '300px';
    if (BSGlobal.mGetSetting(iElement, 'not-found') === 'true') return;
    window[callback] = function () {
        var position = { lat: parseFloat(BSGlobal.mGetSetting(iElement, 'lat')), lng: parseFloat(BSGlobal.mGetSetting(iElement, 'lng')) };
        var view = new google.maps.Map(map, { center: position, zoom: 15 });
        new google.maps.Marker({ position: position, map: view, title: BSGlobal.mGetSetting(iElement, 'marker-name') || '' });
    };
    var script = document.createElement('script');
    script.src = 'https://maps.googleapis.com/maps/api/js?key=' + encodeURIComponent(BSGlobal.mGetSetting(iElement, 'google-api-key')) + '&callback=' + callback;
    document.head.appendChild(script);
});
