// Shared page script. The pages' on-submit checks read this flag; their buttons set it.
var atualizou = false;
