// Animal number analysis, run by ScannrAnalyserenJs: the same rules as BS_ScannrAnalyseren.
var ISO3 = { 528: "NL", 276: "DE", 56: "BE", 208: "DK", 724: "ES", 246: "FI", 250: "FR", 826: "UK", 372: "IE", 380: "IT",
  442: "LU", 620: "PT", 752: "SE", 44: "AT", 300: "EL", 616: "PL", 196: "CY", 233: "EE", 440: "LT", 428: "LV", 203: "CZ",
  348: "HU", 703: "SK", 705: "SI", 642: "RO", 818: "EG", 191: "HR", 123: "RU", 100: "BG", 999: "XX", 998: "EU", 982: "RF", 470: "MT" };
var PL1 = [[501369726, 501681125], [501913026, 502066375], [502326376, 502357425], [502376526, 502384225], [502386076, 502516975],
  [502524626, 502568525], [503693526, 503744925], [504186926, 504252075], [504390426, 504392425], [504394726, 504395725],
  [504405176, 504407025], [504413026, 504416625], [505693526, 505841325]];

function d(s, p) { var c = s.charAt(p - 1); return c >= "0" && c <= "9" ? +c : 0; }
// Sum of the digits at positions 1.. weighted by w (0 skips a position).
function ws(s, w) { var t = 0; for (var i = 0; i < w.length; i++) t += w[i] * d(s, i + 1); return t; }
function tc(t) { return String((10 - t % 10) % 10); }
function m7(n) { return String(n - Math.floor(n / 7) * 7 + 1); }
function val(s) { var m = /^\d+/.exec(s); return m ? +m[0] : 0; }

// The check digit each routine computes for a number (compared by mAnalyse at the rule's position).
var CHECK = {
  NL: function (s) { return String(ws(s, [9, 3, 1, 7, 9, 3, 1, 7]) % 10); },
  SG_NL: function (s) { return String((59 + ws(s, [7, 9, 3, 1, 7, 9, 0, 3, 1, 7, 9, 3])) % 10); },
  BE: function (s) { return String(Math.abs(ws(s, [0, 3, 2, 7, 6, 5, 4, 3, 2]) % 11 - 9) % 10); },
  DE: function (s) { return tc(ws(s, [3, 1, 3, 1, 3, 1, 3, 1, 3, 1])); },
  EE: function (s) { return tc(ws(s, [3, 1, 3, 1, 3, 1, 3, 1, 3])); },
  FI: function (s) { return tc(ws(s, [0, 1, 3, 7, 1, 3, 7, 1, 3, 7])); },
  HU: function (s) { return String(ws(s, [7, 9, 3, 1, 7, 9, 3, 1, 7]) % 10); },
  ES: function (s) { return val(s.substr(3, 4)) >= 200 ? String(ws(s, [0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 1]) % 10) : s.charAt(0); },
  IE: function (s) { return String(9 - ws(s, [8, 7, 8, 7, 8, 7, 8, 0, 7, 8, 7, 8]) % 9); },
  AT: function (s) { return String(ws(s, [2, 1, 2, 1, 2, 1, 0, 2, 1]) % 9 || 9); },
  SE: function (s) { var t = 5; for (var i = 1; i <= 10; i++) { var v = d(s, i) * (i % 2 ? 1 : 2); t += v < 10 ? v : v - 9; } return tc(t); },
  UK: function (s) { return "ABCDEFHIKLMNOPRSTUVWXYZ".charAt(val(s.substr(0, 2) + "0" + s.substr(2, 3) + "0" + s.substr(5, 3)) % 23); },
  UK2: function (s) { return m7(val(s.substr(0, 6) + s.substr(7, 5))); },
  UK3: function (s) { return m7(val(s.substr(0, 11))); },
  PL: function (s) {
    var v = val(s.substr(0, 11));
    for (var i = 0; i < PL1.length; i++) if (v >= PL1[i][0] && v <= PL1[i][1]) return String(1 + (val(s.substr(2, 5)) * 5 + val(s.substr(7, 4))) % 7);
    return tc(ws(s, [3, 1, 3, 1, 3, 1, 3, 1, 3, 1, 3]));
  },
  RO: function (s) {
    var c = s.charAt(2), t = 0;
    if (s.substr(0, 2) == "26" && s.substr(3, 4) == "0010") {
      for (var i = 1; i <= 12; i++) if (i != 3) t += (d(s, i) % 2 ? 3 : 1) * d(s, i);
      if (tc(t) == c) return c;
    }
    if (tc(ws(s, [3, 1, 0, 3, 1, 3, 1, 3, 1, 3, 1, 3])) == c) return c;
    return m7(val(s.substr(0, 2) + s.substr(3))).slice(-1);
  }
};

// A country's rule: [length, position of the check digit (0: none), routine, true where a keyed number may lack its digit].
function rule(land, nr, animalType) {
  switch (land) {
    case "NL": return animalType == 2 ? [12, 7, CHECK.SG_NL] : [9, 9, CHECK.NL, true];
    case "BE": case "LU": return [9, 1, CHECK.BE, true];
    case "DE": return [12, 12, CHECK.DE, true];
    case "EE": return [10, 10, CHECK.EE];
    case "FI": return [10, 1, CHECK.FI];
    case "HU": return [10, 10, CHECK.HU];
    case "SE": return [11, 11, CHECK.SE, true];
    case "ES": return [12, 1, CHECK.ES];
    case "IE": return [12, 8, CHECK.IE];
    case "PL": return [12, 12, CHECK.PL];
    case "AT": return [9, 7, CHECK.AT];
    case "RO": return [12, 3, CHECK.RO];
    case "UK": return animalType == 2 ? [12, 12, CHECK.UK3] : nr.length <= 9 ? [9, 9, CHECK.UK, true] : [12, 7, CHECK.UK2];
  }
  return [12, 0];
}

function mAnalyse(reportCountry, animalType, inputType, inputMethod, tagCountry, tagNumber) {
  var r = { TagCountry: null, TagNumber: null, TagWorkNumber: null, IsValid: false, Remark: "" };
  var land = String(tagCountry || "").toUpperCase(), nr = String(tagNumber || "").replace(/[^0-9A-Za-z]/g, "").toUpperCase(), m;
  if ((m = /^([A-Z]{2})(.*)$/.exec(nr))) { land = m[1]; nr = m[2]; }
  if (/^\d{15,16}$/.test(nr)) {
    var iso2 = ISO3[+nr.substr(nr.length - 15, 3)];
    if (!iso2) { r.Remark = nr.length == 16 ? "Bijbesteld nr 16 pos, geen herkenbare landcode: " + nr : "Scannr wordt niet herkend!"; return r; }
    if (land && land != iso2) { r.Remark = "Nummer hoort niet bij dit land!"; return r; }
    land = iso2; nr = nr.slice(-12);
  }
  if (!land || !nr) { r.Remark = "Scannr wordt niet herkend!"; return r; }
  var known = false;
  for (var k in ISO3) if (ISO3[k] == land) known = true;
  if (!known) { r.Remark = land + ": Land niet in landtabel"; return r; }
  var meldland = ["NL", "", "HU", "BE"][reportCountry - 1] || "";
  if (inputType == 2 && meldland && meldland != land) { r.Remark = "Invoer paspoort voor dit land niet mogelijk."; return r; }

  var u = rule(land, nr, animalType), len = u[0], pos = u[1], check = u[2];
  if (!/^\d+$/.test(land == "UK" && len == 9 ? nr.substr(0, 8) : nr)) { r.Remark = "Scannr wordt niet herkend!"; return r; }
  while (nr.length > len && nr.charAt(0) == "0") nr = nr.substr(1);
  // A number keyed without its check digit gets it, in front where the digit stands first.
  if (u[3] && nr.length == len - 1) nr = pos == 1 ? check("0" + nr) + nr : nr + check(nr + "0");
  r.TagCountry = land;
  r.TagNumber = land + nr;
  var skip = land == "BE" || land == "LU" ? 1 : land == "NL" ? 9 : 0, bare = "";
  for (var i = 1; i <= nr.length; i++) if (i != skip) bare += nr.charAt(i - 1);
  r.TagWorkNumber = bare.slice(-4);
  if (nr.length > len || (pos && nr.length != len)) { r.Remark = "Lengte niet juist"; return r; }
  if (pos && check(nr) != nr.charAt(pos - 1)) { r.Remark = "Controlecijfer ongelijk: " + check(nr); return r; }
  r.IsValid = true;
  return r;
}
