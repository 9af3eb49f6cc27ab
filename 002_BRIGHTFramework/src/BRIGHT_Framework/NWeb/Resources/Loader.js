/* Loader: the "Please wait..." popup. It shows from the start of the page and hides once the page
   has loaded (also when the browser brings a page back from its history, and after each partial
   update); LoaderDefault.mShow() and mHide(), which ribbon items and groups call, show and hide
   the page's (last) Loader. */
var LoaderDefault = { mShow: function () { }, mHide: function () { } };
BSGlobal.mRegister('Loader', function (iElement) {
    BSGroup.call(this, iElement);
    var self = this;
    LoaderDefault = this;
    iElement.style.left = '50%';
    iElement.style.top = '30%';
    iElement.style.transform = 'translate(-50%, -50%)';
    iElement.style.zIndex = '20';
    iElement.style.background = '#fff';
    this.mHide();
    window.addEventListener('pageshow', function () { self.mHide(); });
    if (typeof Sys !== 'undefined' && Sys.WebForms) Sys.WebForms.PageRequestManager.getInstance().add_endRequest(function () { self.mHide(); });
});
