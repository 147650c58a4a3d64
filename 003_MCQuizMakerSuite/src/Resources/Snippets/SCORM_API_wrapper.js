// Finds the SCORM 2004 run-time API of the learning management system that launched this page
// and wraps its calls. Every function returns false (or '') when no LMS is there, so the quiz
// also runs on its own.
var SCORMapi = null;
function SCORMFindAPI(win){
 var hops = 0;
 while (win && !win.API_1484_11 && win.parent && win.parent != win && hops < 10){ win = win.parent; hops++; }
 return (win && win.API_1484_11) ? win.API_1484_11 : null;
}
function SCORMGetAPI(){
 if (SCORMapi == null){
  try{ SCORMapi = SCORMFindAPI(window); if (SCORMapi == null && window.opener) SCORMapi = SCORMFindAPI(window.opener); }catch(e){ SCORMapi = null; }
 }
 return SCORMapi;
}
function SCORMInitialize(){ var a = SCORMGetAPI(); return a != null && String(a.Initialize('')) == 'true'; }
function SCORMTerminate(){ var a = SCORMGetAPI(); return a != null && String(a.Terminate('')) == 'true'; }
function SCORMGetValue(name){ var a = SCORMGetAPI(); return a == null ? '' : String(a.GetValue(name)); }
function SCORMSetValue(name, value){ var a = SCORMGetAPI(); return a != null && String(a.SetValue(name, value)) == 'true'; }
function SCORMCommit(){ var a = SCORMGetAPI(); return a != null && String(a.Commit('')) == 'true'; }
function SCORMLastError(){ var a = SCORMGetAPI(); return a == null ? '' : String(a.GetLastError()); }
