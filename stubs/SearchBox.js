// STAND-IN for the hospital system's shared search-box script, which is not part of this project.
// start.sh copies it into site/js; the page's head links it after BirthEntry.js.
// - The mother's number (txtPatientNo): Enter or a change clicks the hidden btnSearchPatient.
// - The children entry row's number (txtFooterPatientNo): Enter or a change with a number clicks
//   btnCheckPtno; Enter with the box empty clicks btnLoadNewPatientdetails (a new-born).
// - Each coded box gets its list from the lookup stand-in (/IP/Lookup.ashx) as a datalist; the code of
//   the entry whose text the box holds goes into the hidden field beside it (none matches: emptied).
// Handlers are delegated, so they keep working after the UpdatePanel's partial postbacks.

// Box, list and hidden code field. Repeater ids carry a prefix (rptDOctor_ctl01_): the field has the same.
var SearchBoxes = [
    ['txtFooterDoctor', 'doctor', 'hdndocode'],
    ['txtReason', 'reason', 'hdReasonCode'],
    ['txtdelivery', 'delivery', 'hidFootDelivery'],
    ['txtdeliverytype', 'deliverytype', 'hidFootDeliveryType'],
    ['txtgravida', 'gravida', 'hidFootGravida'],
    ['txtpara', 'para', 'hidFootPara'],
    ['txtSBDeathEntrd', 'doctor', 'hdfooterDoctorCode'],
    ['txtSBicdCategory', 'icdcategory', 'hdSBIcdCategory'],
    ['txtSBicdCode', 'icd', 'hdSBicdCode'],
    ['txtAdmDoctor', 'doctor', 'hdnAdmdocode'],
    ['txtAdmType', 'admtype', 'hdnAdmtypeCode'],
    ['txtAdmReason', 'reason', 'hdnAdmreason'],
    ['txtAdmBed', 'bed', 'hdnBedCode']
];

var SearchBoxLists = {};

// The box entry of an element (its id is the box's name, or ends in _name), and the id prefix.
function SearchBoxOf(element) {
    var id = element.id || '';
    for (var i = 0; i < SearchBoxes.length; i++) {
        var name = SearchBoxes[i][0];
        if (id == name || id.slice(-name.length - 1) == '_' + name) {
            return { box: SearchBoxes[i], prefix: id.slice(0, id.length - name.length) };
        }
    }
    return null;
}

// Loads a list once into a datalist outside the UpdatePanel; the promise gives its rows.
function SearchBoxList(name) {
    if (!SearchBoxLists[name]) {
        SearchBoxLists[name] = $.getJSON('Lookup.ashx', { list: name }).done(function (rows) {
            var datalist = $('<datalist></datalist>').attr('id', 'SearchBox_' + name).appendTo('body');
            $.each(rows, function (i, row) {
                $('<option></option>').attr('value', row.text).appendTo(datalist);
            });
        });
    }
    return SearchBoxLists[name];
}

// Clicks a hidden server button for the number in a box. Enter always searches; a change does unless
// Enter already searched that number (leaving the box after Enter is a change too).
function SearchBoxClick(box, buttonId, enter) {
    var number = $.trim($(box).val());
    if (!enter && $(box).data('searched') === number) return;
    $(box).data('searched', number);
    document.getElementById(buttonId).click();
}

$(document).on('keydown', '#txtPatientNo', function (e) {
    if (e.which == 13) {
        e.preventDefault();
        SearchBoxClick(this, 'btnSearchPatient', true);
    }
});

$(document).on('change', '#txtPatientNo', function () {
    SearchBoxClick(this, 'btnSearchPatient');
});

$(document).on('keydown', "input[id$='_txtFooterPatientNo']", function (e) {
    if (e.which == 13) {
        e.preventDefault();
        if ($.trim($(this).val()) == '') {
            document.getElementById('btnLoadNewPatientdetails').click();
        } else {
            SearchBoxClick(this, 'btnCheckPtno', true);
        }
    }
});

$(document).on('change', "input[id$='_txtFooterPatientNo']", function () {
    if ($.trim($(this).val()) != '') {
        SearchBoxClick(this, 'btnCheckPtno');
    }
});

$(document).on('focusin', 'input[type=text]', function () {
    var found = SearchBoxOf(this);
    if (found) {
        $(this).attr({ list: 'SearchBox_' + found.box[1], autocomplete: 'off' });
        SearchBoxList(found.box[1]);
    }
});

$(document).on('keydown', 'input[type=text]', function (e) {
    if (e.which == 13 && SearchBoxOf(this)) {
        e.preventDefault();
    }
});

$(document).on('input', 'input[type=text]', function () {
    var found = SearchBoxOf(this);
    if (!found) return;
    var text = $(this).val();
    SearchBoxList(found.box[1]).done(function (rows) {
        var chosen = $.grep(rows, function (row) { return row.text == text; })[0];
        $('#' + found.prefix + found.box[2]).val(chosen ? chosen.code : '');
        if (found.box[1] == 'bed') {
            // The admission panel shows the bed's room type and keeps its codes.
            $('#txtAdmRoomType').val(chosen ? chosen.roomTypeName : '');
            $('#hdnAdmRoomType').val(chosen ? chosen.roomTypeCode : '');
            $('#hdnAdmRcCode').val(chosen ? chosen.roomCategory : '');
        }
    });
});
