// Tidies the search fields as they are left.
// A patient number is compared trimmed and in capitals.
function GetPatientNumber(field) {
    field.value = $.trim(field.value).toUpperCase();
}

// A number shorter than its full length gets leading zeros, so 123 in a 6-digit field is 000123.
function GetNumber(field, length) {
    var value = $.trim(field.value);
    field.value = /^\d+$/.test(value) && value.length < length ? ('0'.repeat(length) + value).slice(-length) : value;
}
