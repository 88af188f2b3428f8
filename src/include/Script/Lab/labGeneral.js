// Lab pages' shared script: messages, the bill and patient look-up of ResultPrintBlockUnBlock.aspx, and its Save and Cancel buttons.
var labLookedUp = null;

function ShowError(title, message) {
    alert(title + ': ' + message);
}

function labPageMethod(name, data, done) {
    $.ajax({
        type: 'POST', url: 'ResultPrintBlockUnBlock.aspx/' + name, data: JSON.stringify(data),
        contentType: 'application/json; charset=utf-8', dataType: 'json',
        success: function (r) { done(r.d); },
        error: function () { ShowError('Error', 'Something wrong happens '); }
    });
}

function labLookUp(searchType, ctl) {
    if (ctl.value.trim() === '') return;
    labPageMethod('GetResultDetails', { searchType: searchType, searchValue: ctl.value.trim() }, function (d) {
        labLookedUp = d ? JSON.parse(d) : null;
        var r = labLookedUp || {};
        $('#lblPtName').text(r.PT_NAME || '');
        $.each({ pdCode: 'PD_CODE', BmcSlno: 'BMC_SLNO', BmcCnt: 'BMC_CNT', TestPdCode: 'TEST_PD_CODE', PtNo: 'PT_NO' }, function (field, col) {
            $('#hid' + field + ', #hidUB' + field).val(r[col] || '');
        });
        if (!labLookedUp) ShowError('Error', 'No result found for ' + ctl.value.trim());
    });
}

function GetBIllNumber(ctl) { labLookUp('BW', ctl); }

function GetPatientNumber(ctl) { labLookUp('PW', ctl); }

function GetPatientDetails() {
    if (labLookedUp) alert('Patient: ' + labLookedUp.PT_NO + ' ' + labLookedUp.PT_NAME);
    else ShowError('Error', 'Look up a bill or patient first');
}

window.addEventListener('load', function () {
    var query = new URLSearchParams(location.search);
    $('#btnSaveBlockprint').on('click', function () {
        labPageMethod('SavePrintUnBlock', {
            paramData: {
                Pd_CODE: $('#hidpdCode').val(), BmcSlno: $('#hidBmcSlno').val(), BmcCnt: $('#hidBmcCnt').val(),
                testPD_CODE: $('#hidTestPdCode').val(), PtNo: $('#hidPtNo').val(),
                chkAll: $('#chkApplayToAllResutlSameBill').is(':checked') ? 'Y' : 'N', Reason: $('#txtReason').val(), Mode: 'B',
                Dblveri: query.get('Dblveri') || 'N', FromVerification: query.get('FromVerification') || 'N'
            }
        }, function (d) {
            if (d === 'T') alert('Result print blocked');
            else ShowError('Error', 'Result print not blocked: look up a result and enter a reason');
        });
    });
    $('#btnCancel').on('click', function () { $('#txtReason').val(''); $('#chkApplayToAllResutlSameBill').prop('checked', false); });
    $('#btnUBCancel').on('click', function () { $('#txtUBReason').val(''); $('#chkUbCheckAll').prop('checked', false); });
});
