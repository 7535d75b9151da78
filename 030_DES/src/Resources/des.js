// Highlights the navigation bar link of the page shown.
function changeNavBarHighlight(id) {
  var links = ["data-quality-scorecard-link", "available-services-link", "data-health-center-link"];
  for (var i = 0; i < links.length; i++) {
    var el = document.getElementById(links[i]);
    if (el) el.className = (links[i] == id) ? "navLink navLinkSelected" : "navLink";
  }
}
