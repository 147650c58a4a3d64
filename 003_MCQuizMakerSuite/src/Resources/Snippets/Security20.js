<script type="text/javascript">
var checkup='flash';
var Red="";var Yellow="";var Amber=0;var passed=1;var runner=0;var counted=false;var blocked=false;
//**Red********;
//**Yellow***********;
//**Amber**************;
if (Red!="") passed=0;
function triesKey(){ return 'MCQMtries:'+checkup; }
function triesUsed(){ try{ return parseInt(localStorage.getItem(triesKey())||'0',10); }catch(e){ return 0; } }
function Count(){
 if (counted || Amber<=0) return;
 counted=true;
 var n=triesUsed()+1;
 try{ localStorage.setItem(triesKey(), String(n)); }catch(e){}
 if (n>Amber){ blocked=true; passed=0; }
}
function hw1(a,b,c){
 if (passed==1) return;
 var p=prompt(blocked ? 'You have used all the tries allowed for this quiz. Please enter the administrator password:' : 'Please enter the password for this quiz:','');
 if (p==null) return;
 if (!blocked && p==Red){ passed=1; return; }
 if (Yellow!="" && p==Yellow){ passed=1; blocked=false; try{ localStorage.removeItem(triesKey()); }catch(e){} return; }
 alert('Sorry, the password is not correct.');
}
if (window.addEventListener) window.addEventListener('load', function(){ Count(); if (passed==0) hw1('Zero','','LD'); }, false);
</script>
