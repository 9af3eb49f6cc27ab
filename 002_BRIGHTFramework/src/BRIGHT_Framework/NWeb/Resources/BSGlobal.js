/* The framework's client core, in its plainest form: each element with a bs-class gets the script
   object registered for that class; its parts are found by bs-master (owner) and bs-id (role). */
var BSGlobal = (function () {
    var classes = {};
    function init() {
        var list = document.querySelectorAll('[bs-class]');
        for (var i = 0; i < list.length; i++) {
            var element = list[i], ctor = classes[element.getAttribute('bs-class')];
            if (ctor && !element.bsObject) element.bsObject = new ctor(element);
        }
    }
    return {
        mRegister: function (iClass, iConstructor) { classes[iClass] = iConstructor; },
        mGetObjectById: function (iId) { var element = document.getElementById(iId); return element ? element.bsObject : null; },
        mGetPart: function (iMaster, iId) { return document.querySelector('[bs-master="' + iMaster + '"][bs-id="' + iId + '"]'); },
        mGetSetting: function (iElement, iName) { return iElement.getAttribute('bs-settings-' + iName); },
        mInit: init
    };
})();
document.addEventListener('DOMContentLoaded', BSGlobal.mInit);
if (typeof Sys !== 'undefined' && Sys.Application) Sys.Application.add_load(BSGlobal.mInit);
