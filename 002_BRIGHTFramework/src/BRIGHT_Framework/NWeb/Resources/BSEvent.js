/* BSEvent: mCancel stops an event (its default action and its way up the page) and gives false,
   so a button's custom script "return BSEvent.mCancel(event);" ends the click there. */
var BSEvent = {
    mCancel: function (iEvent) {
        if (iEvent) {
            iEvent.preventDefault();
            iEvent.stopPropagation();
        }
        return false;
    }
};
