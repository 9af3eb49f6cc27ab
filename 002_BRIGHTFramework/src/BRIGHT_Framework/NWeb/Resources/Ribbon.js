/* NavigationRibbon: the left and right arrows scroll the groups; each group and item gets its
   behaviour from RibbonGroup.js and RibbonGroupItem.js. The items' own onclick navigates or posts
   back (after LoaderDefault.mShow() where the page has a Loader). */
BSGlobal.mRegister('NavigationRibbon', function (iElement) {
    var groups = BSGlobal.mGetPart(iElement.id, 'groups');
    groups.style.overflow = 'hidden';
    groups.style.whiteSpace = 'nowrap';
    [['navigation-left', -80], ['navigation-right', 80]].forEach(function (iNavigation) {
        var arrow = BSGlobal.mGetPart(iElement.id, iNavigation[0]);
        if (arrow) arrow.addEventListener('click', function () { groups.scrollLeft += iNavigation[1]; });
    });
    Array.prototype.forEach.call(groups.children, function (iGroup) { BSRibbonGroup(iGroup); });
});
