// Client functions that the Birth Entry page's registered scripts and markup call.

// Shows a message (kind: Warning, Info or Error) at the top of the page; a click hides it.
function ShowError(kind, message) {
    var box = $('#divMessage');
    if (box.length == 0) {
        box = $('<div id="divMessage" role="alert" onclick="$(this).hide();"></div>').appendTo('body');
        box.css({ position: 'fixed', top: '10px', left: '30%', width: '40%', padding: '10px', zIndex: 1000,
            background: '#fff', border: '2px solid #888', cursor: 'pointer', textAlign: 'center' });
    }
    box.css('border-color', kind == 'Error' ? '#c00' : kind == 'Warning' ? '#d80' : '#080');
    box.text(kind + ': ' + message).show();
}

// Delete confirmation: on yes the hidden BtnDelete button posts back.
function UserMsgBox(message, title) {
    if (confirm(title + '\n\n' + message)) {
        document.getElementById('BtnDelete').click();
    }
}

function UserMesgBox(message, title) {
    return confirm(title + '\n\n' + message);
}

// Asks the question put into #divconfirmation1; on yes goes to the Advance page as btnAdvance does.
// The page has no such element and the question is set before the call, so one waits, hidden, in the head.
$('<div id="divconfirmation1"></div>').appendTo('head');
function ShowAdvanceDialog() {
    if (confirm($('#divconfirmation1').text())) {
        window.location.href = 'IPAdvance.aspx?from=BE&ptno=' + encodeURIComponent($.trim($('#txtPatientNo').val()));
    }
}

// Date pickers: dd/MM/yyyy hh:mm:ss tt for the child and still-birth dates, dd/MM/yyyy for the others.
function DrawPicker() {
    $("input[id$='txtChildBdate']").datetimepicker({ format: 'd/m/Y h:i:s A', formatTime: 'h:i A' });
}

function DrawPicker1() {
    $("input[id$='txtSBDate']").datetimepicker({ format: 'd/m/Y h:i:s A', formatTime: 'h:i A' });
}

function dateload() {
    $("input[id$='txtauthorityinformed']").datetimepicker({ format: 'd/m/Y', timepicker: false });
}

function dateloadRptDate() {
    $("input[id$='txtRptdDate']").datetimepicker({ format: 'd/m/Y', timepicker: false });
}

// Lets only digits (and control keys) into a box.
function NumbersOnly(e) {
    var key = e.which || e.keyCode;
    return key < 32 || (key >= 48 && key <= 57);
}

// The admission panel's visible Save posts the hidden server button btnAdmSave.
$(document).on('click', '#btnAdmissionSave', function () {
    $('#btnAdmSave').click();
});

// The server clicks this hidden button once the new-born details are loaded: the entry row is then
// a new registration, which needs no patient number.
$(document).on('click', '#btLoadNewPatientDetails', function () {
    $("input[id$='hdfooterRegStatus']").val('N');
});
